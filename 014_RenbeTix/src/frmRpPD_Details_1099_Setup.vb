' Lets the user pick which optional fields (SSAN, federal EIN, date, check) the 1099 details
' report shows, keeping each choice as a company setting under "Report:PD_Details_1099". Load
' copies the four flags into check boxes; OK writes them back and closes, while Cancel closes
' without writing.
Option Strict On
Option Explicit On

Partial Public Class frmRpPD_Details_1099_Setup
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
        ' Each default string goes through VB's string-to-Boolean conversion, so "1" gives True
        ' and "0" gives False; values saved by OK come back as "True" or "False" and convert the
        ' same way.
        Dim bOK As Boolean
        With go_Company
            bOK = CType(.GetSetting("Report:PD_Details_1099", "SSAN", "1"), Boolean)
            Me.chkSSAN.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details_1099", "FederalEIN", "0"), Boolean)
            Me.chkFederalEIN.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details_1099", "Date", "0"), Boolean)
            Me.chkDate.Checked = bOK
            bOK = CType(.GetSetting("Report:PD_Details_1099", "Check", "0"), Boolean)
            Me.chkCheck.Checked = bOK
        End With
    End Sub

    Private Sub btnOK_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnOK.Click
        With go_Company
            ' These key names must match the ones read on load exactly, or a saved choice would
            ' never be read back.
            .SaveSetting("Report:PD_Details_1099", "SSAN", CStr(Me.chkSSAN.Checked))
            .SaveSetting("Report:PD_Details_1099", "FederalEIN", CStr(Me.chkFederalEIN.Checked))
            .SaveSetting("Report:PD_Details_1099", "Date", CStr(Me.chkDate.Checked))
            .SaveSetting("Report:PD_Details_1099", "Check", CStr(Me.chkCheck.Checked))
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs _
            ) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormHelpRequested( _
            ByVal sender As Object, _
            ByVal hlpevent As System.Windows.Forms.HelpEventArgs _
            ) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on to a parent control, so only
        ' this report's help topic opens.
        hlpevent.Handled = True
        Call Support.cGenB.ShowHelpTopic(fMain, "RpPD1099_Details")
    End Sub

#End Region


End Class
