' Lets the user pick which of seven optional sections the details report shows, keeping each
' choice as a company setting under "Report:PD_Details". Load fills the check boxes from the
' stored flags, falling back to per-key defaults; OK saves all seven and closes, while Cancel
' closes without saving, so edits persist only through OK.
Option Strict On
Option Explicit On

Partial Public Class frmRpPD_Details_Setup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " My Stuff "
    Private Sub frmRpSetup_Details_Load( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles MyBase.Load
        ' Defaults turn SSAN, Leave and Company Paid Ded on ("1") and the rest off ("0"); VB
        ' converts "1"/"0" and the "True"/"False" strings that OK saves into Booleans alike.
        Dim bOK As Boolean
        With go_Company
            bOK = CType(.GetSetting("Report:PD_Details", "SSAN", "1"), Boolean)
            Me.chkSSAN.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details", "Number", "0"), Boolean)
            Me.chkEmNumber.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details", "Leave", "1"), Boolean)
            Me.chkLeave.Checked = bOK
            ' The two company-paid keys contain spaces, and load and save must spell them
            ' identically for a choice to round-trip.
            bOK = CType(.GetSetting("Report:PD_Details", "Company Paid Tax", "0"), Boolean)
            Me.chkCoPaid_Tax.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details", "Company Paid Ded", "1"), Boolean)
            Me.chkCoPaid_Ded.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details", "Date", "0"), Boolean)
            Me.chkDate.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details", "Check", "0"), Boolean)
            Me.chkCheck.Checked = bOK
        End With
    End Sub

    Private Sub btnOK_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnOK.Click
        With go_Company
            ' Each setting is written as CStr of the check state, giving "True" or "False", which
            ' the load conversion reads back.
            .SaveSetting("Report:PD_Details", "SSAN", CStr(Me.chkSSAN.Checked))
            .SaveSetting("Report:PD_Details", "Number", CStr(Me.chkEmNumber.Checked))
            .SaveSetting("Report:PD_Details", "Leave", CStr(Me.chkLeave.Checked))
            .SaveSetting("Report:PD_Details", "Company Paid Tax", CStr(Me.chkCoPaid_Tax.Checked))
            .SaveSetting("Report:PD_Details", "Company Paid Ded", CStr(Me.chkCoPaid_Ded.Checked))
            .SaveSetting("Report:PD_Details", "Date", CStr(Me.chkDate.Checked))
            .SaveSetting("Report:PD_Details", "Check", CStr(Me.chkCheck.Checked))
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnCancel.Click
        ' Closing without saving leaves the stored flags as they were, so the next open shows the
        ' last saved choices.
        Me.Close()
    End Sub

    Private Sub FormHelpRequested( _
            ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs _
            ) Handles MyBase.HelpRequested
        ' Setting Handled keeps the help request from reaching a parent control, so only this
        ' report's topic is shown.
        hlpevent.Handled = True
        Call Support.cGenB.ShowHelpTopic(fMain, "RpPD_Details")
    End Sub

#End Region


End Class
