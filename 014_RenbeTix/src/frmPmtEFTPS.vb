' Builds an EFTPS deposit for one tax payment and writes it to a file that a separately installed
' EFTPS program imports. Opening the form restores the saved program choice into cboEFTPS, and
' that selection change runs Fill. Fill reads the payment and company settings, fills the text
' boxes and stores the period, settlement date and verify code in variant-specific formats.
' btnExport_Click reads those fields back to build a single pipe-delimited (North) or
' comma-delimited (South, South102) record, writes it, then flags and saves the payment.
' btnClose_Click writes the PIN, user id, program choice and paths back to company settings.
Imports System.IO
Imports RenbeTix.Support

Public Class frmPmtEFTPS

    ''' <summary>
    ''' Keeps the payment that Fill reads and that a successful export marks and saves; the starting
    ''' size of 560 by 260 matches the collapsed Advanced layout set in chkAdvanced_CheckedChanged.
    ''' </summary>
    Friend Sub New(ByVal ao_Pmt As clsPmt)

        MyBase.New()

        InitializeComponent()

        mo_Pmt = ao_Pmt

        Me.Size = New System.Drawing.Size(560, 260)

    End Sub
    Private mc_Amount As Decimal
    Private ms_TIN As String
    ''' <summary>
    ''' Holds a fixed quarter-end date until Fill reformats it into the chosen variant's period
    ''' format, which is the form written to the export record.
    ''' </summary>
    Private ms_Period As String
    ''' <summary>
    ''' Settlement date already formatted per variant; the South branch of the export parses it back
    ''' with CDate to validate it.
    ''' </summary>
    Private ms_Settlement As String
    Private ms_Reason As String
    Private ms_VerifyCode As String
    Private mo_Pmt As clsPmt

    ''' <summary>
    ''' Values line up with cboEFTPS item positions 0, 1 and 2, so SelectedIndex is compared against
    ''' them directly; South102 shares every South rule and only adds trailing fields to the export
    ''' record.
    ''' </summary>
    Private Enum enEftps
        North
        South
        South102
    End Enum

    ''' <summary>
    ''' Runs on every change of cboEFTPS, so every derived field is rebuilt for the newly chosen
    ''' variant rather than carried over.
    ''' </summary>
    Private Sub Fill()

        mc_Amount = mo_Pmt.PaymentAmount

        ms_TIN = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "")

        ms_Reason = "5"

        ' Worked example: an amount converted to the string "1234.50" yields "21" (see
        ' South_Verify_Code).
        ms_VerifyCode = South_Verify_Code(mo_Pmt.PaymentAmount)

        Select Case mo_Pmt.Anchor
            Case cEnum.DpoAnchor.PAYROLL
                txtTaxType.Text = "Form 941 Taxes"

                ' QuarterApply is zero based, so 0 maps to the March date and 3 to the December
                ' date; FUTA always uses the December date.
                Select Case mo_Pmt.QuarterApply
                    Case 0 : ms_Period = "3/1/2006"
                    Case 1 : ms_Period = "6/1/2006"
                    Case 2 : ms_Period = "9/1/2006"
                    Case 3 : ms_Period = "12/1/2006"
                End Select
            Case cEnum.DpoAnchor.FUTA
                txtTaxType.Text = "FUTA Taxes"
                ms_Period = "12/1/2006"
        End Select

        txtPIN.Text = go_Company.GetSetting("EFTPS", "North Pin", "")
        txtAmount.Text = Format(mc_Amount, "0.00")
        txtTin.Text = ms_TIN
        ' Shows the quarter text from the unconverted date, so this must run before the variant
        ' branch below overwrites ms_Period.
        txtPeriod.Text = cGenB.DateToQuarterString(CDate(ms_Period))
        txtSettlement.Text = Format(mo_Pmt.DateOfPayment, "MM/dd/yyyy")
        txtUserId.Text = go_Company.GetSetting("EFTPS", "UserId", "")

        ' The same period becomes "2006/06" for North and "0606" for South when QuarterApply is 1,
        ' and the settlement date uses a four-digit year for North and a two-digit year for South.
        Select Case cboEFTPS.SelectedIndex
            Case enEftps.North
                ms_Period = Format(CDate(ms_Period), "yyyy/MM")
                ms_Settlement = Format(mo_Pmt.DateOfPayment, "MM/dd/yyyy")
                Select Case mo_Pmt.Anchor
                    Case cEnum.DpoAnchor.FUTA : txtQual.Text = "09405"
                    Case cEnum.DpoAnchor.PAYROLL : txtQual.Text = "94105"
                End Select

                ' The fallback values passed to GetSetting are the same paths that
                ' btnDefault_Click restores.
                txtExportFile.Text = go_Company.GetSetting("EFTPS", "North Export File", "C:\EFTPS\EFTPS.TXT")
                txtExportExe.Text = go_Company.GetSetting("EFTPS", "North Exe", "C:\EFTPS\EFTPS.EXE")
                txtExportParam.Text = go_Company.GetSetting("EFTPS", "North Params", "")

                ' North records do not carry a user id, so the field is hidden and the export does
                ' not check it.
                lblUserId.Visible = False
                txtUserId.Visible = False

            Case enEftps.South, enEftps.South102
                ms_Period = Format(CDate(ms_Period), "MMyy")
                ms_Settlement = Format(mo_Pmt.DateOfPayment, "MM/dd/yy")
                Select Case mo_Pmt.Anchor
                    Case cEnum.DpoAnchor.FUTA : txtQual.Text = "0940"
                    Case cEnum.DpoAnchor.PAYROLL : txtQual.Text = "9410"
                End Select
                txtReasonCode.Text = "5"

                txtVerify.Text = ms_VerifyCode
                txtExportFile.Text = go_Company.GetSetting("EFTPS", "South Export File", "C:\EFTPS32\PAYROLL.DLM")
                txtExportExe.Text = go_Company.GetSetting("EFTPS", "South Exe", "C:\EFTPS32\MSACCESS.EXE")
                txtExportParam.Text = go_Company.GetSetting("EFTPS", "South Params", "/runtime /wrkgrp C:\EFTPS32\SYSTEM.MDA C:\EFTPS32\eftpspc.mdb")

                lblUserId.Visible = True
                txtUserId.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' Adds every character that IsNumeric accepts and then adds the count of those characters,
    ''' padding results below ten with a leading zero. Example: "1234.50" has the digits
    ''' 1,2,3,4,5,0, which sum to 15; six digits give 21, returned as "21". "1.00" gives a sum of 1
    ''' plus a count of 3, which is 4, returned as "04".
    ''' </summary>
    Private Function South_Verify_Code(ByVal astrAmount As String) As String

        Dim lint_Idx As Integer
        Dim lstr_Char As String
        Dim lint_Sum, lint_Count As Integer

        For lint_Idx = 0 To astrAmount.Length - 1
            lstr_Char = astrAmount.Substring(lint_Idx, 1)
            If IsNumeric(lstr_Char) Then
                lint_Sum += CInt(lstr_Char)
                lint_Count += 1
            End If
        Next lint_Idx

        lint_Sum += lint_Count

        Return CStr(IIf(lint_Sum < 10, "0" & lint_Sum, lint_Sum))

    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested( _
            ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
            Handles MyBase.HelpRequested

        ' Marking the event handled keeps the default help handling from also running on F1.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "PmtEFTPS")

    End Sub

    Private Sub btnExportBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportBrowse.Click

        Dim lstr_Dir As String
        Dim lstr_Filename As String

        ' Path methods throw on malformed text, so an unusable path falls back to the application
        ' folder and the name "eftps.txt".
        Try
            lstr_Dir = System.IO.Path.GetDirectoryName(txtExportFile.Text)
            lstr_Filename = System.IO.Path.GetFileName(txtExportFile.Text)
        Catch
            lstr_Dir = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            lstr_Filename = "eftps.txt"
        End Try

        ' Any exception from the dialog is ignored and the export path is left unchanged.
        Try

            With New OpenFileDialog
                .Title = "Export File"
                .InitialDirectory = lstr_Dir
                .Filter = "Text File (*.txt)|*.txt|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = lstr_Filename
                .DefaultExt = "txt"
                If .ShowDialog() = DialogResult.OK Then
                    txtExportFile.Text = .FileName
                End If
            End With

        Catch
        End Try

    End Sub

    Private Sub btnExeBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExeBrowse.Click

        With New OpenFileDialog
            .Title = "Run Program"
            .CheckFileExists = True
            .Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
            .FilterIndex = 0
            .FileName = "EFTPS.EXE"
            .DefaultExt = "exe"

            If .ShowDialog() = DialogResult.OK Then
                txtExportExe.Text = .FileName
            End If
        End With

    End Sub

    ''' <summary>
    ''' Only changes the boxes; nothing is stored until btnClose_Click saves the settings.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        Select Case cboEFTPS.SelectedIndex
            Case enEftps.North
                txtExportFile.Text = "C:\EFTPS\EFTPS.TXT"
                txtExportExe.Text = "C:\EFTPS\EFTPS.EXE"
                txtExportParam.Text = ""

            Case enEftps.South, enEftps.South102
                txtExportFile.Text = "C:\EFTPS32\PAYROLL.DLM"
                txtExportExe.Text = "C:\EFTPS32\MSACCESS.EXE"
                txtExportParam.Text = "/runtime /wrkgrp C:\EFTPS32\SYSTEM.MDA C:\EFTPS32\eftpspc.mdb"

        End Select

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Without Retain Pin the stored PIN is blanked, so Fill shows an empty PIN the next time
        ' the form opens; both variants share the "North Pin" key.
        If chkRetainPin.Checked Then
            go_Company.SaveSetting("EFTPS", "North Pin", txtPIN.Text.Trim)
        Else
            go_Company.SaveSetting("EFTPS", "North Pin", "")
        End If

        go_Company.SaveSetting("EFTPS", "UserId", txtUserId.Text.Trim)

        ' The saved index is what frmPmtEFTPS_Load restores, which in turn triggers Fill.
        go_Company.SaveSetting("EFTPS", "EFTPS Program", cboEFTPS.SelectedIndex.ToString)
        go_Company.SaveSetting("EFTPS", "Retain Pin", chkRetainPin.Checked.ToString)

        ' Paths are stored under North or South keys, so switching variants keeps a separate set
        ' of paths for each.
        Select Case cboEFTPS.SelectedIndex
            Case enEftps.North
                go_Company.SaveSetting("EFTPS", "North Export File", txtExportFile.Text.Trim)
                go_Company.SaveSetting("EFTPS", "North Exe", txtExportExe.Text.Trim)
                go_Company.SaveSetting("EFTPS", "North Params", txtExportParam.Text.Trim)
            Case enEftps.South, enEftps.South102
                go_Company.SaveSetting("EFTPS", "South Export File", txtExportFile.Text.Trim)
                go_Company.SaveSetting("EFTPS", "South Exe", txtExportExe.Text.Trim)
                go_Company.SaveSetting("EFTPS", "South Params", txtExportParam.Text.Trim)
        End Select

        Close()

    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        Dim lstr_FederalLiability As String
        Dim lstr_SocSecMck As String
        Dim lstr_IncomeTax As String, lobj_PmtLine As clsPmtLine

        ' Picks the three breakdown amounts by line anchor; a missing line leaves its string as
        ' Nothing, which VB concatenation writes as an empty field.
        For Each lobj_PmtLine In mo_Pmt.LineAL
            Select Case lobj_PmtLine.Anchor
                Case cEnum.DpoLineAnchor.MEDICARE_MATCH
                    lstr_SocSecMck = Format(lobj_PmtLine.Amount, "0.00")
                Case cEnum.DpoLineAnchor.INCOMEWAGE_TAX
                    lstr_IncomeTax = Format(lobj_PmtLine.Amount, "0.00")
                Case cEnum.DpoLineAnchor.FEDERAL_LIABILITY
                    lstr_FederalLiability = Format(lobj_PmtLine.Amount, "0.00")
            End Select
        Next

        Dim lstr_Data As String = ""

        Select Case cboEFTPS.SelectedIndex
            ' North record, pipe separated: TIN, PIN, form number, the qualifier shown in txtQual,
            ' amount, period, settlement, then flags where only the fourth differs (Y for FUTA).
            ' Payroll adds a count of 3 followed by code and amount pairs 001 to 003.
            Case enEftps.North
                lstr_Data &= ms_TIN & "|"
                lstr_Data &= txtPIN.Text.Trim & "|"

                Select Case mo_Pmt.Anchor
                    Case cEnum.DpoAnchor.FUTA : lstr_Data &= "940|"
                        lstr_Data &= "09405|"
                    Case cEnum.DpoAnchor.PAYROLL : lstr_Data &= "941|"
                        lstr_Data &= "94105|"
                End Select

                ' The amount is concatenated with its default string conversion, not the "0.00"
                ' format used for the line amounts.
                lstr_Data &= mc_Amount & "|"
                lstr_Data &= ms_Period & "|"
                lstr_Data &= ms_Settlement & "|"
                lstr_Data &= "N|N|N|"

                If mo_Pmt.Anchor = cEnum.DpoAnchor.FUTA Then
                    lstr_Data &= "Y|"
                Else
                    lstr_Data &= "N|"
                End If

                lstr_Data &= "N|P| |New| | |"
                Select Case mo_Pmt.Anchor
                    Case cEnum.DpoAnchor.FUTA : lstr_Data &= " |"
                    Case cEnum.DpoAnchor.PAYROLL : lstr_Data &= "3|"
                        lstr_Data &= "001|" & lstr_IncomeTax & "|"
                        lstr_Data &= "002|" & lstr_SocSecMck & "|"
                        lstr_Data &= "003|" & lstr_FederalLiability & "|"
                End Select

            Case enEftps.South, enEftps.South102
                ' South exports stop before any file is touched when the user id is blank or the
                ' settlement date is today or falls on a weekend.
                If txtUserId.Text.Trim.Length = 0 Then
                    MessageBox.Show("User Id field can not be left blank.", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Parses the "MM/dd/yy" text that Fill stored, so Fill must have run for this
                ' variant first.
                If Date.Today = CDate(ms_Settlement) _
                        Or Weekday(CDate(ms_Settlement)) = vbSunday _
                        Or Weekday(CDate(ms_Settlement)) = vbSaturday Then

                    MessageBox.Show("Settlement date can not be the current date or fall on a weekend.", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                lstr_Data &= txtUserId.Text.Trim & ","
                lstr_Data &= ms_TIN & ","

                Select Case mo_Pmt.Anchor
                    Case cEnum.DpoAnchor.FUTA : lstr_Data &= "0940,"
                    Case cEnum.DpoAnchor.PAYROLL : lstr_Data &= "9410,"
                End Select

                lstr_Data &= ms_Reason & ","
                lstr_Data &= ms_Period & ","
                lstr_Data &= mc_Amount & ","
                lstr_Data &= ms_VerifyCode & ","
                lstr_Data &= ms_Settlement & ","
                lstr_Data &= "0,0,0,0,0,"

                ' FUTA sends a count of 0 and zero-dollar fields; payroll sends a count of 3 and
                ' the three breakdown amounts, and both end with the same run of zero
                ' placeholders.
                Select Case mo_Pmt.Anchor
                    Case cEnum.DpoAnchor.FUTA : lstr_Data &= "0,$0.00,$0.00,$0.00,$0.00,$0.00,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,1,,,"

                    Case cEnum.DpoAnchor.PAYROLL
                        lstr_Data &= "3,"
                        lstr_Data &= lstr_IncomeTax & ","
                        lstr_Data &= lstr_SocSecMck & ","
                        lstr_Data &= lstr_FederalLiability & ","
                        lstr_Data &= "$0.00,$0.00,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,,$0.00,1,,,"
                End Select

                lstr_Data &= txtPIN.Text.Trim

                ' South102 differs from South only in these five extra trailing fields after the
                ' PIN.
                If cboEFTPS.SelectedIndex = enEftps.South102 Then
                    lstr_Data &= ",,0,0,,"
                End If

        End Select

        ' The file holds one record terminated by a line break.
        lstr_Data &= ControlChars.NewLine

        Dim lobj_ExportFile As New FileInfo(txtExportFile.Text.Trim)

        If lobj_ExportFile.Exists Then
            If MessageBox.Show("File " & lobj_ExportFile.FullName & ControlChars.NewLine _
                        & "Already exists. Do you want to overwrite it?", "Export File Exists", _
                     MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If

        Dim lobj_Writer As StreamWriter

        Try
            ' The StreamWriter replaces any existing file, which is why the overwrite prompt runs
            ' first.
            lobj_Writer = New StreamWriter(lobj_ExportFile.FullName)
            lobj_Writer.Write(lstr_Data)

            ' Runs only after the write succeeds; the payment is flagged as paid by EFTPS with
            ' check number -2 and saved. An exception from Save also reaches the generic catch
            ' below.
            mo_Pmt.EFTPSIsActive = True
            mo_Pmt.EFTPSAmount = mo_Pmt.PaymentAmount
            mo_Pmt.EFTPSNumber = "EFTPS"
            mo_Pmt.CheckNumber = -2
            mo_Pmt.Save()

            MessageBox.Show("EFTPS Export File Created.", "EFTPS Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch lx_DirNotFound As DirectoryNotFoundException

            MessageBox.Show("Directory '" & lobj_ExportFile.DirectoryName & "' is invalid or does not exsits.  Verify the path and try again.", _
                "Directory Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Catch

            MessageBox.Show("An error occurred while trying to write export file.", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            ' The writer stays Nothing if its constructor threw, so it is closed only when it was
            ' created.
            If lobj_Writer IsNot Nothing Then
                lobj_Writer.Close()
            End If

        End Try

    End Sub

    Private Sub btnEFTPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEFTPS.Click

        Try

            ' Using disposes only the Process object; the started program keeps running after the
            ' handler returns.
            Using loObj_Process As New Process

            loObj_Process.StartInfo.FileName = txtExportExe.Text
            loObj_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal

            If txtExportParam.Text.Trim.Length > 0 Then
                loObj_Process.StartInfo.Arguments = txtExportParam.Text.Trim
            Else
                loObj_Process.StartInfo.Arguments = ""
            End If

            loObj_Process.Start()
            End Using

        Catch lx_Win As System.ComponentModel.Win32Exception
            MessageBox.Show("Can't find: " & txtExportExe.Text.Trim & ", or else it is not an executable program.", "Unable to Execute Program", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Catch lx As Exception
            MessageBox.Show(lx.Message, "Unable to Execute Program", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub chkAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged

        ' Expanding to 340 pixels tall shows the panel with the paths and parameters; collapsing
        ' restores the constructor's 260.
        If chkAdvanced.Checked Then
            Me.Size = New System.Drawing.Size(560, 340)
            chkAdvanced.Text = "Advanced <<"
            pnl.Visible = True
        Else
            Me.Size = New System.Drawing.Size(560, 260)
            chkAdvanced.Text = "Advanced >>"
            pnl.Visible = False
        End If
    End Sub

    Private Sub cboEFTPS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEFTPS.SelectedIndexChanged

        Fill()

    End Sub

    Private Sub frmPmtEFTPS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Changing SelectedIndex from its initial value raises cboEFTPS_SelectedIndexChanged, so
        ' Fill runs here; the stored value is the index written in btnClose_Click, defaulting to 0
        ' (North).
        cboEFTPS.SelectedIndex = CType(go_Company.GetSetting("EFTPS", "EFTPS Program", "0"), Integer)
        ' The stored text comes from Boolean.ToString in btnClose_Click, so CType turns it back
        ' into a Boolean.
        chkRetainPin.Checked = CType(go_Company.GetSetting("EFTPS", "Retain Pin", "FALSE"), Boolean)

        grpTech.Visible = go_Program.TechSupport

    End Sub

End Class
