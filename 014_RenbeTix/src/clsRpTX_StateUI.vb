' Setup dialog and report logic for a quarterly state unemployment insurance return. Generate
' checks permission, finds the state's SUI deduction, takes period payroll totals from
' clsRpTax.PyAddup and fills the shared list mo_RpDataAL with labelled rows, some of them
' placeholders. Generate_Final then fills the credit, interest and penalty rows from per-quarter
' settings, keeps a running total and writes it into the "Total" row. PrintPage draws the header
' fields, monthly employee counts and every row on a single page. The shared list carries state
' between these calls, so Generate must run before Generate_Final, and both before PrintPage.
Imports System.Data.OleDb

Partial Public Class frmRpTX_StateUI_Setup
    Inherits System.Windows.Forms.Form

    ' TXs: AK, IA, KY, LA, NJ, PA, WA
#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Turns Enter (character 13) into a Tab so focus moves to the next control, but only when the
    ''' user's tab-on-enter setting is on; marking the key handled stops the control from also
    ''' acting on the Enter.
    ''' </summary>
    Private Sub txtMonth1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonth3.KeyPress, txtMonth2.KeyPress, txtMonth1.KeyPress, txt5.KeyPress, txt4.KeyPress, txt3.KeyPress, txt2.KeyPress, txt1.KeyPress, txt0.KeyPress, chkRound.KeyPress, chk_WA_Zero.KeyPress, chk_CA_DE6_VoluntaryDI.KeyPress, chk_CA_DE6_Stockholder.KeyPress, chk_CA_DE6_Sickpay.KeyPress, chk_CA_DE6_Religious.KeyPress, chk_CA_DE6_NoPayroll.KeyPress, chk_CA_DE6_Final.KeyPress, txtIAExceed.KeyPress, chkIADiskette.KeyPress, txtIACounty.KeyPress, chkIAReason4.KeyPress, chkIAReason3.KeyPress, chkIAReason2.KeyPress, chkIAReason1.KeyPress, txt_MA_Form1.KeyPress, rdo_MA_Form1_Other.KeyPress, rdo_MA_Form1_Partnership.KeyPress, rdo_MA_Form1_Individual.KeyPress, rdo_MA_Form1_Estate.KeyPress, rdo_MA_Form1_Trust.KeyPress, rdo_MA_Form1_Corporation.KeyPress, txt_WA_IIF_Work.KeyPress, txt_WA_IIF_SubClass.KeyPress, txt_WA_IIF_Class.KeyPress, txt_WA_IIF_Account.KeyPress, cbo_WA_IIF_Base.KeyPress, txt_WA_5208_ExemptCount.KeyPress, txt_WA_5208_ExemptAmount.KeyPress, txt_WA_5208_Remit.KeyPress, rdo_WA_Other.KeyPress, rdo_WA_Partnership.KeyPress, rdo_WA_LLC.KeyPress, rdo_WA_Individual.KeyPress, rdo_WA_Corp.KeyPress, dtp_CA_DE6_FinalDate.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then System.Windows.Forms.SendKeys.Send("{TAB}") : e.Handled = True
    End Sub

    ''' <summary>
    ''' Keeps each month field a whole number: non-numeric text becomes "0", and CInt rounds
    ''' decimals to even, so "3.7" becomes "4" and "2.5" becomes "2". Validation is never cancelled,
    ''' so focus can always leave the field.
    ''' </summary>
    Private Sub txtMonthX_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMonth1.Validating, txtMonth2.Validating, txtMonth3.Validating
		Dim lo_Control As TextBox = CType(sender, TextBox) ' Do this because we aren't allowing XML to create typed textboxes

		If Not IsNumeric(lo_Control.Text) Then
			lo_Control.Text = "0"

		Else
			lo_Control.Text = CInt(lo_Control.Text)

		End If

	End Sub

	''' <summary>
	''' Normalises amount fields to two decimals: "12.5" becomes "12.50" and blank or non-numeric
	''' text becomes "0.00".
	''' </summary>
	Private Sub txtX_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIAExceed.Validating, txt_WA_5208_ExemptAmount.Validating, txt0.Validating, txt1.Validating, txt3.Validating, txt2.Validating, txt4.Validating, txt5.Validating
		Dim lo_Control As TextBox = CType(sender, TextBox) ' Do this because we aren't allowing XML to create typed textboxes

		If Not IsNumeric(lo_Control.Text) Then
			lo_Control.Text = "0.00"

		Else
			lo_Control.Text = Format(CDec(lo_Control.Text), "0.00")

		End If

	End Sub

    ''' <summary>
    ''' Unlike the other amount fields, a non-numeric remit value is cleared to empty rather than
    ''' set to zero, so "not entered" stays distinct from 0.00.
    ''' </summary>
    Private Sub txt_WA_5208_Remit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_WA_5208_Remit.Validating
        If IsNumeric(Me.txt_WA_5208_Remit.Text) Then
            Me.txt_WA_5208_Remit.Text = Format(CDec(Me.txt_WA_5208_Remit.Text), "0.00")
        Else
            Me.txt_WA_5208_Remit.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Seeds the font dialog from settings stored under "Report:" plus the controller's Tag, and
    ''' saves the choice back only on OK. Without stored values this is Courier New, 11.5, style 0
    ''' (regular).
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim lo_FontDialog As New System.Windows.Forms.FontDialog
        Dim ls_FontName As String
        Dim ld_FontSize As Single
        Dim ll_FontStyle As FontStyle

        ls_FontName = go_Company.GetSetting("Report:" & go_RpController.Tag, "Font Name", "Courier New")
        ld_FontSize = CSng(go_Company.GetSetting("Report:" & go_RpController.Tag, "Font Size", "11.5"))
        ' The style is stored as its numeric enum value and read back through CInt.
        ll_FontStyle = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Font Style", 0))
        Dim lo_SeedFont As New Font(ls_FontName, ld_FontSize, ll_FontStyle)
        lo_FontDialog.Font = lo_SeedFont

        ' Hides the strikeout, underline and colour options, so only name, size and style are
        ' chosen.
        lo_FontDialog.ShowEffects = False

        If lo_FontDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            go_Company.SaveSetting("Report:" & go_RpController.Tag, "Font Name", lo_FontDialog.Font.Name)
            go_Company.SaveSetting("Report:" & go_RpController.Tag, "Font Size", CStr(lo_FontDialog.Font.Size))
            go_Company.SaveSetting("Report:" & go_RpController.Tag, "Font Style", CStr(lo_FontDialog.Font.Style))
        End If
        ' Both the dialog and the seed font are disposed, whether or not the user pressed OK.
        lo_FontDialog.Dispose()
        lo_SeedFont.Dispose()
    End Sub

    ''' <summary>
    ''' Save runs before DialogResult is set, so Setup only reports True after the values have been
    ''' stored.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' F1 and the Help button share ShowHelp; setting Handled stops the request from being
    ''' processed further after the controller's help is shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        go_RpController.ShowHelp_Setup()
    End Sub

    ''' <summary>
    ''' The final-return date can only be edited while the final-return box is checked.
    ''' </summary>
    Private Sub chk_CA_DE6_Final_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_CA_DE6_Final.CheckedChanged
        Me.lbl_CA_DE6_FinalDate.Enabled = Me.chk_CA_DE6_Final.Checked
        Me.dtp_CA_DE6_FinalDate.Enabled = Me.chk_CA_DE6_Final.Checked
    End Sub

    Private Sub chk_CA_DE7_Final_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_CA_DE7_Final.CheckedChanged
        Me.lbl_CA_DE7_FinalDate.Enabled = Me.chk_CA_DE7_Final.Checked
        Me.dtp_CA_DE7_FinalDate.Enabled = Me.chk_CA_DE7_Final.Checked
    End Sub

    ''' <summary>
    ''' All three radio buttons share this handler because a change to any of them can change
    ''' rdoNJ_Private; the worker count is only enabled for the private option.
    ''' </summary>
    Private Sub rdoNJ_State_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNJ_Combination.CheckedChanged, rdoNJ_Private.CheckedChanged, rdoNJ_State.CheckedChanged
        lblNJ_Workers.Enabled = Me.rdoNJ_Private.Checked
        txtNJ_Workers.Enabled = Me.rdoNJ_Private.Checked

    End Sub

    ''' <summary>
    ''' Proper-cases the text on leaving the field, only when the user's auto-capitals setting is
    ''' on.
    ''' </summary>
    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_WA_IIF_Work.Validating
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = RenbeTix.Support.cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    ''' <summary>
    ''' The free-text entity description is only editable when "Other" is selected.
    ''' </summary>
    Private Sub rdo_MA_Form1_Other_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo_MA_Form1_Other.CheckedChanged
        Me.txt_MA_Form1.Enabled = Me.rdo_MA_Form1_Other.Checked
    End Sub
End Class
Public Class clsRpTX_StateUI ' AK, IA, KY, LA, NJ, PA, WA

    'Variables

    Public Shared mo_RpDataAL As New ArrayList

    ''' <summary>
    ''' One printed line of the return. In Generate_Final, Multiplier 1 adds Amount to the running
    ''' total, -1 subtracts it, and 0 leaves the total alone. Action selects which rows have their
    ''' Amount replaced there.
    ''' </summary>
    Public Structure RpDataType '1 record of data
        Dim Verbiage As String
        Dim Amount As Decimal
        Dim Multiplier As Integer 'zero, plus, negative
        Dim Action As String 'credit, interest, penalty, total, none
    End Structure

    'Procedures

    Public Shared Function Setup() As Boolean

        ' Shows the setup form modally; the result is True only when the form closed with OK,
        ' which btnOK sets after saving.
        Dim lo_Form As New frmRpTX_StateUI_Setup

        lo_Form.ShowDialog()
        If lo_Form.DialogResult = Windows.Forms.DialogResult.OK Then Setup = True Else Setup = False
        lo_Form.Dispose()

    End Function

    Public Shared Sub Generate(ByVal as_State As String)

        Dim ll_IdSuiDed As Integer
        Dim ll_IdEmUiDed As Integer
        Dim lo_Command As OleDbCommand
        Dim lo_Py As RenbeTix.clsRpTax.PyAddupType

        Dim udt_RpData As clsRpTX_StateUI.RpDataType

        ' Check permission
        If modMain.go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.Forms) Then
            ' This section is OK
            modMain.go_RpController.PermissionOK = True
        Else
            ' Without permission the list is not rebuilt; PermissionOK = False makes PrintPage
            ' draw a no-permission page instead of data.
            modMain.go_RpController.EnableSetupButton = False
            modMain.go_RpController.PermissionOK = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Clears rows from any earlier run so repeated generation does not append duplicates.
        mo_RpDataAL.Clear()

        lo_Command = New OleDbCommand
        lo_Command.Connection = go_Company.Connection

        ' Determine DedNum for SUI

        lo_Command.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & CStr(93) & " AND TaxState = ?"
        ' The state is passed as a parameter; a Nothing state is sent as an empty string.
        lo_Command.Parameters.AddWithValue("@TaxState", If(as_State, ""))
        ll_IdSuiDed = CInt(lo_Command.ExecuteScalar)

        ' Period totals for the controller's start and end dates; DedData is indexed by the
        ' deduction Id found above.
        lo_Py = clsRpTax.PyAddup(modMain.go_RpController.DateStart, modMain.go_RpController.DateEnd, False, True)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        udt_RpData.Verbiage = "Total wages paid"
        ' Total wages are subject plus exempt wages, e.g. 10,000.00 subject and 500.00 exempt
        ' gives 10,500.00.
        udt_RpData.Amount = lo_Py.DedData(ll_IdSuiDed).Subject + lo_Py.DedData(ll_IdSuiDed).Exempt
        udt_RpData.Multiplier = 0
        udt_RpData.Action = "None"
        mo_RpDataAL.Add(udt_RpData)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        udt_RpData.Verbiage = "Exempt amount"
        udt_RpData.Amount = lo_Py.DedData(ll_IdSuiDed).Exempt
        udt_RpData.Multiplier = 0
        udt_RpData.Action = "None"
        mo_RpDataAL.Add(udt_RpData)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        ' A WageBase of -1 is the case the code labels as having no wage base.
        If lo_Py.DedData(ll_IdSuiDed).WageBase = -1 Then
            udt_RpData.Verbiage = "No wage base specified"
        Else
            udt_RpData.Verbiage = "Amount in excess of " & Format(lo_Py.DedData(ll_IdSuiDed).WageBase, "$#,##0.00")
        End If
        ' Excess is subject wages less taxable wages (Pot), e.g. 10,000.00 subject with a 7,000.00
        ' taxable portion gives 3,000.00.
        udt_RpData.Amount = lo_Py.DedData(ll_IdSuiDed).Subject - lo_Py.DedData(ll_IdSuiDed).Pot
        udt_RpData.Multiplier = 0
        udt_RpData.Action = "None"
        mo_RpDataAL.Add(udt_RpData)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        udt_RpData.Verbiage = "Taxable wages"
        udt_RpData.Amount = lo_Py.DedData(ll_IdSuiDed).Pot
        udt_RpData.Multiplier = 0
        udt_RpData.Action = "None"
        mo_RpDataAL.Add(udt_RpData)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        ' The escaped \% prints a literal percent sign without multiplying by 100, so a stored
        ' rate of 2.7 shows as "2.70%" and 3.4125 as "3.4125%".
        udt_RpData.Verbiage = "Company tax at " & Format(lo_Py.DedData(ll_IdSuiDed).Rate, "#0.00####\%")
        udt_RpData.Amount = lo_Py.DedData(ll_IdSuiDed).Amount
        ' The wage rows above use Multiplier 0 and are informational; the tax row uses 1 so it
        ' counts toward the amount due.
        udt_RpData.Multiplier = 1
        udt_RpData.Action = "None"
        mo_RpDataAL.Add(udt_RpData)

        ' Only these three states get an employee-tax row; the branch uses the controller's State,
        ' not the as_State argument.
        Select Case modMain.go_RpController.State
            Case "AK", "NJ", "PA"

                ' Determine DedNum for employee UI tax

                lo_Command.Parameters.Clear()
                ' The parameter list was cleared because these lookups take no placeholder; each
                ' state looks up its own Anchor value.
                If modMain.go_RpController.State = "AK" Then
                    lo_Command.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & CStr(100)
                ElseIf modMain.go_RpController.State = "NJ" Then
                    lo_Command.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & CStr(420)
                ElseIf modMain.go_RpController.State = "PA" Then
                    lo_Command.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & CStr(480)
                End If

                ll_IdEmUiDed = CInt(lo_Command.ExecuteScalar)

                udt_RpData = New clsRpTX_StateUI.RpDataType

                udt_RpData.Verbiage = "Employee tax at " & Format(lo_Py.DedData(ll_IdEmUiDed).Rate, "#0.00####\%")
                udt_RpData.Amount = lo_Py.DedData(ll_IdEmUiDed).Amount
                udt_RpData.Multiplier = 1
                udt_RpData.Action = "None"
                mo_RpDataAL.Add(udt_RpData)
        End Select

        ' The credit, interest and penalty rows start at zero and are filled by Generate_Final;
        ' credit uses -1 so it reduces the amount due.
        udt_RpData = New clsRpTX_StateUI.RpDataType

        udt_RpData.Verbiage = "Credit"
        udt_RpData.Amount = 0
        udt_RpData.Multiplier = -1
        udt_RpData.Action = "Credit"
        mo_RpDataAL.Add(udt_RpData)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        udt_RpData.Verbiage = "Interest"
        udt_RpData.Amount = 0
        udt_RpData.Multiplier = 1
        udt_RpData.Action = "Interest"
        mo_RpDataAL.Add(udt_RpData)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        udt_RpData.Verbiage = "Penalty"
        udt_RpData.Amount = 0
        udt_RpData.Multiplier = 1
        udt_RpData.Action = "Penalty"
        mo_RpDataAL.Add(udt_RpData)

        udt_RpData = New clsRpTX_StateUI.RpDataType

        ' The total row must stay last and has Multiplier 0, so Generate_Final sets its Amount to
        ' the running total without adding it to itself.
        udt_RpData.Verbiage = "Amount due"
        udt_RpData.Amount = 0
        udt_RpData.Multiplier = 0
        udt_RpData.Action = "Total"
        mo_RpDataAL.Add(udt_RpData)

        ' The report is always a single page.
        modMain.go_RpController.TotalPages = 1

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Public Shared Sub Generate_Final()

        Dim li_Ndx As Integer
        Dim udt_RpData As clsRpTX_StateUI.RpDataType
        Dim ldec_Total As Decimal
        Dim ls_Section As String
        Dim ls_Prefix As String

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ldec_Total = 0

        ' Settings section and key prefix, e.g. state "PA" with DateEnd in quarter 2 gives section
        ' "TX_PA_StateUI" and keys such as "Qtr 2 Credit".
        ls_Section = "TX_" & modMain.go_RpController.State & "_StateUI"
        ls_Prefix = "Qtr " & CStr(RenbeTix.Support.cGen.Quarter(modMain.go_RpController.DateEnd)) & " "

        ' Order matters: each row adds to the total before the "Total" row is reached. With
        ' company tax 189.00, employee tax 10.00, credit 20.00, interest 1.50 and penalty 0,
        ' amount due is 180.50.
        For li_Ndx = 0 To mo_RpDataAL.Count - 1
            udt_RpData = DirectCast(mo_RpDataAL(li_Ndx), clsRpTX_StateUI.RpDataType)

            Select Case udt_RpData.Action
                Case "Credit" : udt_RpData.Amount = CDec(modMain.go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Credit", "0"))
                Case "Interest" : udt_RpData.Amount = CDec(modMain.go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Interest", "0"))
                Case "Penalty" : udt_RpData.Amount = CDec(modMain.go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Penalty", "0"))
                Case "Total" : udt_RpData.Amount = ldec_Total
            End Select

            ' Rows with Multiplier 0 (wage figures and the total itself) do not change the running
            ' total.
            Select Case udt_RpData.Multiplier
                Case 1 : ldec_Total = ldec_Total + udt_RpData.Amount
                Case -1 : ldec_Total = ldec_Total - udt_RpData.Amount
            End Select

            ' Rounding happens after the row has been added, so the total collects unrounded
            ' values. Two rows of 10.004 each show 10.00, while the total 20.008 shows 20.01.
            If CBool(modMain.go_Company.GetSetting("Report:" & ls_Section, "Rounding", "0")) Then udt_RpData.Amount = RenbeTix.Support.cGen.Round(udt_RpData.Amount, RenbeTix.Support.cEnum.Round.Penny)
            ' RpDataType is a structure, so udt_RpData is an unboxed copy; without writing it back
            ' the changes would be lost.
            mo_RpDataAL.Item(li_Ndx) = udt_RpData
            ' PrintPage increments PageNumber before drawing, so resetting it to 0 makes printing
            ' start at page 1.
            modMain.go_RpController.PageNumber = 0
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

        Dim lf_Australia(5) As Single
        Dim lf_Scale As Single
        Dim li_Ndx As Integer
        Dim li_FontHeight As Integer
        Dim li_LineIncrement As Integer
        Dim ls_Section As String
        Dim ls_Prefix As String
        Dim ls_Line As String
        Dim lf_Width As Single
        Dim lf_YPos As Single

        ' <------------- screen/font ------------------->

        Dim lo_Font As Font

        Dim lb_Brush As Brush
        Dim l_Controller As clsCoState

        ' Without permission only the heading and a no-permission notice are drawn.
        If Not modMain.go_RpController.PermissionOK Then

            lf_YPos = clsRpSupport.Heading(PArgs, modMain.go_RpController, modMain.go_Company.Name, modMain.go_RpController.Title, modMain.go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, lf_YPos)
            Exit Sub
        End If

        Dim lo_FontHeading As Font = modMain.go_RpController.HeadingFont
        lo_Font = modMain.go_RpController.BodyFont

        ' Set up standard fonts
        lb_Brush = Brushes.Black
        li_FontHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))
        li_LineIncrement = CInt(lo_FontHeading.GetHeight(PArgs.Graphics))

        ' Do headings
        lf_Scale = modMain.go_RpController.PageWidth / 750
        If lf_Scale > 1 Then lf_Scale = 1
        lf_Australia(0) = modMain.go_RpController.PageLeft + 140
        lf_Australia(1) = lf_Australia(0) + (420 * lf_Scale)
        lf_Australia(4) = lf_Australia(1)
        lf_Australia(3) = lf_Australia(4) - (80 * lf_Scale)
        lf_Australia(2) = lf_Australia(3) - (80 * lf_Scale)

        ' Do headings
        If modMain.go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
            ' We aren't done

            modMain.go_RpController.PageNumber += 1

            ' While measuring, each new page records the list index it starts at.
            If modMain.go_RpController.MeasurePages Then
                modMain.go_RpController.TotalPages += 1
                modMain.go_RpController.FirstIndex(modMain.go_RpController.TotalPages) = modMain.go_RpController.PrintIndex
            End If

            lf_YPos = clsRpSupport.Heading(PArgs, modMain.go_RpController, modMain.go_Company.Name, modMain.go_RpController.Title, modMain.go_RpController.DateString)

        End If

        ' <------------- preparation ------------------->

        ' Prepare to print this page

        ls_Section = "TX_" & modMain.go_RpController.State & "_StateUI"
        ls_Prefix = "Qtr " & CStr(RenbeTix.Support.cGen.Quarter(modMain.go_RpController.DateEnd)) & " "

        ' <------------- printout ------------------->

        With PArgs.Graphics

            ' FEIN is off unless enabled; the account number below is on by default ("1").
            If CBool(go_Company.GetSetting("Report:" & ls_Section, "Include FEIN", "0")) Then

                lf_YPos = lf_YPos + li_FontHeight

                .DrawString("Federal EIN:", lo_Font, lb_Brush, lf_Australia(0), lf_YPos)
                ls_Line = modMain.go_Company.GetSetting("Federal", "EIN", "")
                lf_Width = .MeasureString(ls_Line, lo_Font).Width
                .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(1) - lf_Width, lf_YPos)

                lf_YPos = lf_YPos + li_FontHeight

            End If

            If CBool(go_Company.GetSetting("Report:" & ls_Section, "Include Account Number", "1")) Then

                lf_YPos = lf_YPos + li_FontHeight

                .DrawString("Account number:", lo_Font, lb_Brush, lf_Australia(0), lf_YPos)
                ' The UI account number comes from a clsCoState built for the report's state.
                l_Controller = New clsCoState(modMain.go_RpController.State)
                ls_Line = l_Controller.AccountUI
                lf_Width = .MeasureString(ls_Line, lo_Font).Width
                .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(1) - lf_Width, lf_YPos)

                lf_YPos = lf_YPos + li_FontHeight

            End If

            lf_YPos = lf_YPos + li_FontHeight

            ' Months

            ls_Line = "1st Month"
            ' Month headings and counts are right-aligned on columns 2–4, the same right edges
            ' used for the values beneath them.
            lf_Width = .MeasureString(ls_Line, lo_Font).Width
            .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(2) - lf_Width, lf_YPos)

            ls_Line = "2nd Month"
            lf_Width = .MeasureString(ls_Line, lo_Font).Width
            .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(3) - lf_Width, lf_YPos)

            ls_Line = "3rd Month"
            lf_Width = .MeasureString(ls_Line, lo_Font).Width
            .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(4) - lf_Width, lf_YPos)

            lf_YPos = lf_YPos + li_FontHeight

            .DrawString("Employees in each month:", lo_Font, lb_Brush, lf_Australia(0), lf_YPos)

            ' Employee counts are printed as stored text for this quarter, defaulting to "0".
            ls_Line = modMain.go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Month 1 Employee Count", "0")
            lf_Width = .MeasureString(ls_Line, lo_Font).Width
            .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(2) - lf_Width, lf_YPos)

            ls_Line = modMain.go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Month 2 Employee Count", "0")
            lf_Width = .MeasureString(ls_Line, lo_Font).Width
            .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(3) - lf_Width, lf_YPos)

            ls_Line = modMain.go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Month 3 Employee Count", "0")
            lf_Width = .MeasureString(ls_Line, lo_Font).Width
            .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(4) - lf_Width, lf_YPos)

            lf_YPos = lf_YPos + li_FontHeight

            ' Data

            For li_Ndx = 0 To mo_RpDataAL.Count - 1

                lf_YPos = lf_YPos + li_FontHeight

                Dim udt_RpData As clsRpTX_StateUI.RpDataType = DirectCast(mo_RpDataAL(li_Ndx), clsRpTX_StateUI.RpDataType)
                ' Verbiage

                .DrawString(udt_RpData.Verbiage, lo_Font, lb_Brush, lf_Australia(0), lf_YPos)

                ' Amount

                ls_Line = Format(udt_RpData.Amount, "0.00")
                lf_Width = .MeasureString(ls_Line, lo_Font).Width
                .DrawString(ls_Line, lo_Font, lb_Brush, lf_Australia(1) - lf_Width, lf_YPos)

                lf_YPos = lf_YPos + li_FontHeight

            Next li_Ndx

        End With

        ' Printing always ends after this page, which matches TotalPages = 1 from Generate.
        PArgs.HasMorePages = False

    End Sub


End Class
