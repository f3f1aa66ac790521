' A dialog that edits the settings of the certified project object passed to its constructor:
' title, location, contract, contractor role, which income records to include, how work is
' classified, and whether sex and race are included. Load copies the object's values into the
' controls. Picking a records option refills a second list from a database table through the
' shared company connection. OK requires a title, writes the controls back and calls the object's
' own Save, while Cancel closes without writing. Enter-to-Tab and auto-capitals follow the current
' user's settings, and a deductions dialog receives the same project object.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmRpTM_Certified_ProjSetup
    ''' <summary>
    ''' Marks the title box when OK is pressed with a blank title; any key typed in that box clears
    ''' the mark again.
    ''' </summary>
    Private WithEvents erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' The project must be supplied here, before the form loads, because Load and the records list
    ''' handler both read mo_Project.
    ''' </summary>
    Public Sub New(ByVal ao_Project As clsCertifiedProject)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.mo_Project = ao_Project

    End Sub

    ''' <summary>
    ''' The one project object shared by Load, Save, the records list handler (which reads IdDpJb)
    ''' and the deductions dialog.
    ''' </summary>
    Private mo_Project As clsCertifiedProject

    Private Sub frmRpTM_Certified_ProjSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Command As New OleDbCommand
        Dim li_Cnt As Integer

        lo_Command.Connection = go_Company.Connection

        With mo_Project
            txtTitle.Text = .Title
            txtLocation.Text = .Location
            txtContract.Text = .Contract
            ' If the stored value is neither Contractor nor SubContractor, both radio buttons stay
            ' unchecked, and Save then writes Unknown back.
            If .Contractor = clsCertifiedProject.ppProjectContractor.Contractor Then
                rdoContractor.Checked = True
            ElseIf .Contractor = clsCertifiedProject.ppProjectContractor.SubContractor Then
                rdoSubcontractor.Checked = True
            End If

            ' Setting SelectedIndex below raises cboRecords_SelectedIndexChanged, which fills
            ' cboIdDpJb. If .Records matches no item, nothing is selected and the detail list
            ' stays empty.
            cboRecords.DisplayMember = "Display"
            cboRecords.Items.Clear()
            cboRecords.Items.Add(New cListItem("Include all income", clsCertifiedProject.ppRecords.All))
            cboRecords.Items.Add(New cListItem("Include income for only one department", clsCertifiedProject.ppRecords.Dp))
            cboRecords.Items.Add(New cListItem("Include income for only one job code", clsCertifiedProject.ppRecords.J1))
            cboRecords.Items.Add(New cListItem("Include income for only one job class", clsCertifiedProject.ppRecords.J2))
            cboRecords.Items.Add(New cListItem("Include income for only one job category", clsCertifiedProject.ppRecords.J3))
            For li_Cnt = 0 To cboRecords.Items.Count - 1
                If CType(cboRecords.Items(li_Cnt), cListItem).Id = .Records Then
                    cboRecords.SelectedIndex = li_Cnt
                    Exit For
                End If
            Next

            cboWorkClass.Items.Clear()
            cboWorkClass.DisplayMember = "Display"
            cboWorkClass.Items.Add(New cListItem("Use Job Title", clsCertifiedProject.ppWorkClass.JobTitle))
            ' Items two to nine take their captions from GetTitle for custom fields 0 to 7, so the
            ' wording depends on the company's custom titles.
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 0), clsCertifiedProject.ppWorkClass.Custom0))
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 1), clsCertifiedProject.ppWorkClass.Custom1))
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 2), clsCertifiedProject.ppWorkClass.Custom2))
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 3), clsCertifiedProject.ppWorkClass.Custom3))
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 4), clsCertifiedProject.ppWorkClass.Custom4))
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 5), clsCertifiedProject.ppWorkClass.Custom5))
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 6), clsCertifiedProject.ppWorkClass.Custom6))
            cboWorkClass.Items.Add(New cListItem("Use " & clsCoCustom.GetTitle(RenbeTix.Support.cEnumB.EmRc.E, 7), clsCertifiedProject.ppWorkClass.Custom7))
            cboWorkClass.Items.Add(New cListItem("Use Department", clsCertifiedProject.ppWorkClass.Department))
            cboWorkClass.Items.Add(New cListItem("Use Job Code", clsCertifiedProject.ppWorkClass.Job1))
            cboWorkClass.Items.Add(New cListItem("Use Job Class", clsCertifiedProject.ppWorkClass.Job2))
            cboWorkClass.Items.Add(New cListItem("Use Job Category", clsCertifiedProject.ppWorkClass.Job3))

            ' This loop has no Exit For, so if several items matched, the last one would end up
            ' selected.
            For li_Cnt = 0 To cboWorkClass.Items.Count - 1
                If CType(cboWorkClass.Items(li_Cnt), cListItem).Id = .WorkClass Then
                    cboWorkClass.SelectedIndex = li_Cnt
                End If
            Next

            chkSex.Checked = .IncludeSex
            chkRace.Checked = .IncludeRace
        End With

    End Sub

    ''' <summary>
    ''' Copies every control back into the project and then calls the project's own Save. It is only
    ''' called from OK, after the title check.
    ''' </summary>
    Private Sub Save()
        With mo_Project
            .Title = txtTitle.Text
            .Location = txtLocation.Text
            .Contract = txtContract.Text
            If rdoContractor.Checked Then
                .Contractor = clsCertifiedProject.ppProjectContractor.Contractor
            ElseIf rdoSubcontractor.Checked Then
                .Contractor = clsCertifiedProject.ppProjectContractor.SubContractor
            Else
                .Contractor = clsCertifiedProject.ppProjectContractor.Unknown
            End If

            .Records = CType(CType(cboRecords.SelectedItem, cListItem).Id, clsCertifiedProject.ppRecords)
            ' The detail list has no selection when "Include all income" is chosen or the table
            ' returned no rows, and then IdDpJb is stored as 0.
            If cboIdDpJb.SelectedIndex = -1 Then
                .IdDpJb = 0
            Else
                .IdDpJb = CType(cboIdDpJb.SelectedItem, cListItem).Id
            End If

            .WorkClass = CType(CType(cboWorkClass.SelectedItem, cListItem).Id, clsCertifiedProject.ppWorkClass)

            .IncludeRace = chkRace.Checked
            .IncludeSex = chkSex.Checked

            .Save()
        End With
    End Sub

    ''' <summary>
    ''' A title of only spaces trims to "" and counts as blank. The form then stays open with the
    ''' error mark, a warning and focus on the title box; otherwise it saves and closes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtTitle.Text.Trim = "" Then
            erp.SetError(txtTitle, "No Title")
            MessageBox.Show("You must enter a project title.", "No Title", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtTitle.Focus()
        Else
            Save()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without calling Save, so the edits on this form are not written to the project.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboRecords_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRecords.SelectedIndexChanged
        Dim lo_Command As New OleDbCommand
        Dim lo_Reader As OleDbDataReader
        Dim ls_Table As String
        Dim lb_EnableAll As Boolean
        Dim li_Cnt As Integer

        lo_Command.Connection = go_Company.Connection

        ' The list is cleared on every change so entries from the previously chosen table never
        ' linger.
        cboIdDpJb.Items.Clear()
        cboIdDpJb.DisplayMember = "Display"

        With CType(cboRecords.SelectedItem, cListItem)
            lb_EnableAll = False
            ' ls_Table is only set for the four single-item options; the All branch never reaches
            ' the query.
            Select Case .Id
                Case clsCertifiedProject.ppRecords.All
                    lb_EnableAll = True
                Case clsCertifiedProject.ppRecords.Dp
                    ls_Table = "aDp"
                    lblIdDpJb.Text = "Department:"
                Case clsCertifiedProject.ppRecords.J1
                    ls_Table = "aJ1"
                    lblIdDpJb.Text = "Job Code:"
                Case clsCertifiedProject.ppRecords.J2
                    ls_Table = "aJ2"
                    lblIdDpJb.Text = "Job Class:"
                Case clsCertifiedProject.ppRecords.J3
                    ls_Table = "aJ3"
                    lblIdDpJb.Text = "Job Category:"
            End Select

            If lb_EnableAll Then
                lblIdDpJb.Enabled = False
                cboIdDpJb.Enabled = False
            Else
                ' For Dp the text becomes "SELECT Id, Title FROM aDp WHERE Status = 1 ORDER BY
                ' ListPosition". The table name comes only from the fixed cases above.
                lo_Command.CommandText = "SELECT Id, Title FROM " & ls_Table & _
                        " WHERE Status = " & CStr(1) & _
                        " ORDER BY ListPosition"
                lo_Reader = lo_Command.ExecuteReader
                While lo_Reader.Read

                    ' Because Id 1 is never listed, a stored IdDpJb of 1 finds no match and falls
                    ' back to the first entry below.
                    If CType(lo_Reader("Id"), Integer) = 1 Then
                        ' Do nothing. Don't include 'Unassigned'.
                    Else
                        cboIdDpJb.Items.Add(New cListItem(CType(lo_Reader("Title"), String), CType(lo_Reader("Id"), Integer)))
                    End If
                End While
                lo_Reader.Close()
                ' Restores the project's stored IdDpJb if it is present. Otherwise, for example a
                ' 0 left from "all income", the first entry is selected.
                If cboIdDpJb.Items.Count > 0 Then
                    For li_Cnt = 0 To cboIdDpJb.Items.Count - 1
                        If CType(cboIdDpJb.Items(li_Cnt), cListItem).Id = mo_Project.IdDpJb Then
                            cboIdDpJb.SelectedIndex = li_Cnt
                            Exit For
                        End If
                    Next
                    If cboIdDpJb.SelectedIndex = -1 Then
                        cboIdDpJb.SelectedIndex = 0
                    End If
                    lblIdDpJb.Enabled = True
                    cboIdDpJb.Enabled = True
                Else
                    ' Disable anything to do with departments.
                    lblIdDpJb.Enabled = False
                    cboIdDpJb.Enabled = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Any keystroke in the title box clears the blank-title mark before the Enter handling.
    ''' </summary>
    Private Sub txtTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress
        erp.SetError(txtTitle, "")
        ' KeyChar 13 is Enter. When the user's setting is on, a Tab is simulated to move to the
        ' next control, and Handled stops the control from also processing the Enter.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The same Enter-to-Tab behaviour for the other input controls, without the error-mark
    ''' clearing.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIdDpJb.KeyPress, _
    cboRecords.KeyPress, cboWorkClass.KeyPress, chkRace.KeyPress, chkSex.KeyPress, rdoContractor.KeyPress, _
    rdoSubcontractor.KeyPress, txtContract.KeyPress, txtLocation.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

#Region "Auto-Capitals"

    ''' <summary>
    ''' Runs as focus leaves each of the three text boxes and rewrites the text through ProperNoun
    ''' when the user's auto-capitals setting is on.
    ''' </summary>
    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContract.Validating, txtLocation.Validating, txtTitle.Validating
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the deductions dialog modally on the same project object. It is disposed explicitly,
    ''' because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub btnDedSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDedSetup.Click
        Dim lo_Deductions As New frmRpTM_Certified_ProjSetup_Ded(mo_Project)

        lo_Deductions.ShowDialog()
        lo_Deductions.Dispose()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from passing up to parent controls, so F1 shows only
    ''' this form's topic.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Shared by the Help button and F1, so both open the same help topic.
    ''' </summary>
    Private Sub ShowHelp()
        ' Show Help
        cGenB.ShowHelpTopic(modMain.fMain, "RpTM_Certified_Project")
    End Sub

End Class
