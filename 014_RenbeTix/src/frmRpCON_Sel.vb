' Lets the user pick a consolidated employer tax report and then run it, edit its layout or open
' its setup. Three fixed report buttons (940, 940EZ, 941) and the OK, Layout and Setup buttons
' each first replace the shared go_RpController with a controller for the chosen report. They then
' either push this form onto go_FormStack and call Process, open the layout dialog through
' RpLayout, or show a modal setup dialog. On load, the list is filled with generic state reports
' for each state in the company's aCoState table, grouped by state. The list buttons act on
' whichever item is selected.
Option Strict On
Option Explicit On 

Imports RenbeTix.Controls
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumT
Imports RenbeTix.Support
Imports System.Data.OleDb

''' <summary>
''' Allows selection of consolidated employer tax reports (e.g. Form 941).
''' </summary>
Public Class frmRpCON_Sel

    ''' <summary>
    ''' Setting MdiParent after InitializeComponent makes the form open as a child window of fMain.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain
    End Sub

#Region " Form940 "

    ''' <summary>
    ''' The controller must be assigned before RpLayout, because RpLayout hands go_RpController to
    ''' the layout dialog.
    ''' </summary>
    Private Sub rpbCON_Form940_ClickLayout() Handles rpbCON_Form940.ClickLayout
        ' -- Setup and layout report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form940, "**", 0, Nothing)
        Me.RpLayout()
    End Sub

    ''' <summary>
    ''' The controller is replaced even for setup, so go_RpController matches the report whose setup
    ''' dialog is shown.
    ''' </summary>
    Private Sub rpbCON_Form940_ClickSetup() Handles rpbCON_Form940.ClickSetup
        ' -- Setup report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form940, "**", 0, Nothing)
        Dim frmSetup As New frmRpTX_Form940_Setup(RpIdentifier.RpCON_Form940)
        frmSetup.ShowDialog()
    End Sub

    ''' <summary>
    ''' This form is pushed onto go_FormStack before Process runs the report.
    ''' </summary>
    Private Sub rpbCON_940_ClickRun() Handles rpbCON_Form940.ClickRun
        ' -- Run report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form940, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

#End Region

#Region " Form940EZ "

    Private Sub rpbCON_Form940EZ_ClickLayout() _
    Handles rpbCON_Form940EZ.ClickLayout
        ' -- Setup and layout report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form940EZ, "**", 0, Nothing)
        Me.RpLayout()
    End Sub

    ''' <summary>
    ''' Form 940EZ reuses the Form 940 setup dialog, told apart only by the identifier passed in.
    ''' </summary>
    Private Sub rpbCON_Form940EZ_ClickSetup() Handles rpbCON_Form940EZ.ClickSetup
        ' -- Setup report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form940EZ, "**", 0, Nothing)
        Dim frmSetup As New frmRpTX_Form940_Setup(RpIdentifier.RpCON_Form940EZ)
        frmSetup.ShowDialog()
    End Sub

    Private Sub rpbCON_940EZ_ClickRun() Handles rpbCON_Form940EZ.ClickRun
        ' -- Run report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form940EZ, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

#End Region

#Region " Form941 "

    Private Sub rpbCON_Form941_ClickLayout() Handles rpbCON_Form941.ClickLayout
        ' -- Setup and layout report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form941, "**", 0, Nothing)
        Me.RpLayout()
    End Sub

    Private Sub rpbForm941_ClickSetup() _
    Handles rpbCON_Form941.ClickSetup
        ' -- Setup report.
        ' -- Use a default period date for a setup of the report
        ' -- for new companies.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form941, "**", 0, Nothing)
        ' Unlike the 940 dialogs, the 941 setup dialog receives a period computed from today's
        ' date instead of a report identifier.
        Dim frmSetup As New frmRpTX_Form941_Setup(cGen.Quarter(Today))
        frmSetup.ShowDialog()
    End Sub

    Private Sub rpbCON_Form941_ClickRun() Handles rpbCON_Form941.ClickRun
        ' -- Run report.
        go_RpController = New clsRpController(RpIdentifier.RpCON_Form941, "**", 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

#End Region

#Region " All "

    Private Sub btnClose_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnClose.Click
        ' -- Close form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Precondition: the caller has already set go_RpController for the chosen report. The form is
    ''' pushed before the modal layout dialog opens.
    ''' </summary>
    Private Sub RpLayout()
        ' -- Present the layout form.
        Dim frmLayout As New frmRpLayout(go_RpController, True)
        go_FormStack.Push(Me)
        frmLayout.ShowDialog()
    End Sub

    Private Sub frmRpCON_Sel_Load(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        ' -- Form Load Method

        If Not go_Permissions.Checked(UserPermission.rprt_pay_tax_reports) Then
            ' Without the tax report permission, only the three fixed report buttons are disabled;
            ' the state list and its buttons stay usable.
            rpbCON_Form940.LinksEnabled = False
            rpbCON_Form940EZ.LinksEnabled = False
            rpbCON_Form941.LinksEnabled = False
        End If

        ' Fill US Tax (State) Listbox
        Dim oCom As New OleDbCommand
        oCom.Connection = go_Company.Connection
        oCom.CommandText = "SELECT Abbreviation FROM aCoState " & _
            "ORDER BY Abbreviation"
        ' The reader is closed only after the loop, so no other command on this connection may run
        ' while the list is built.
        Dim oRs As OleDbDataReader = oCom.ExecuteReader
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        Dim iR As Integer
        Dim bBlank As Boolean = False
        While oRs.Read
            Dim sAbbrev As String
            sAbbrev = CStr(oRs("Abbreviation"))
            Dim d() As RpIdentifier
            d = clsRpTX_State.GetIdentifiers(sAbbrev)
            ' States for which clsRpTX_State returns no identifiers are skipped and add neither
            ' items nor a separator.
            If Not IsNothing(d) Then
                ' A blank separator goes before every state group except the first. For example,
                ' states CA and NY give the CA reports, a blank line, then the NY reports.
                If bBlank Then
                    lst.Items.Add(New cListItem(" ", "**", 0))
                End If
                bBlank = True
                Dim sTitle As String
                ' Each state report type is mapped to its consolidated counterpart. The item key
                ' holds the state abbreviation and the Id holds that identifier. Identifiers not
                ' matched by these three cases add nothing.
                For iR = 0 To d.GetUpperBound(0)
                    Select Case d(iR)
                        Case RpIdentifier.RpTXStateUI
                            sTitle = clsRpController.GetTitle(RpIdentifier.RpCON_StateUI, sAbbrev, 0)
                            sTitle = sTitle & " (Generic)"
                            lst.Items.Add( _
                                New cListItem( _
                                    sTitle, _
                                    sAbbrev, _
                                    clsRpController.GetSetupButton(RpIdentifier.RpCON_StateUI), _
                                    CInt(RpIdentifier.RpCON_StateUI)))
                        Case RpIdentifier.RpTXStateWageList
                            sTitle = clsRpController.GetTitle(RpIdentifier.RpCON_StateWageList, sAbbrev, 0)
                            sTitle = sTitle & " (Generic)"
                            lst.Items.Add( _
                                New cListItem( _
                                    sTitle, _
                                    sAbbrev, _
                                    clsRpController.GetSetupButton(RpIdentifier.RpCON_StateWageList), _
                                    CInt(RpIdentifier.RpCON_StateWageList)))
                        Case RpIdentifier.rpTXStateWH
                            sTitle = clsRpController.GetTitle(RpIdentifier.RpCON_StateWH, sAbbrev, 0)
                            sTitle = sTitle & " (Generic)"
                            lst.Items.Add( _
                                New cListItem( _
                                    sTitle, _
                                    sAbbrev, _
                                    clsRpController.GetSetupButton(RpIdentifier.RpCON_StateWH), _
                                    CInt(RpIdentifier.RpCON_StateWH)))
                    End Select
                Next
            End If
        End While
        oRs.Close()
        ' The first item is selected, but if it has Id 0 (as the separator check treats it) and
        ' another item exists, the second is selected instead.
        If lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
            If CType(lst.SelectedItem, cListItem).Id = 0 AndAlso lst.Items.Count > 1 Then
                lst.SelectedIndex = 1
            End If
        Else
            ' With an empty list the buttons are disabled, because their handlers cast
            ' SelectedItem to cListItem without checking for nothing.
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        End If

    End Sub

#End Region

#Region " State "

    Private Sub btnOK_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnOK.Click
        ' -- Presents selected report for editing.
        Dim oListItem As cListItem
        ' The item's Id is turned back into the consolidated report identifier, and its key, the
        ' state abbreviation, tells the controller which state to report on.
        oListItem = CType(lst.SelectedItem, cListItem)
        Dim eId As RpIdentifier = CType(oListItem.Id, RpIdentifier)
        Dim sKey As String = oListItem.Key
        go_RpController = New clsRpController(eId, sKey, 0, Nothing)
        go_FormStack.Push(Me)
        go_RpController.Process()
    End Sub

    Private Sub btnLayout_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnLayout.Click
        ' -- Presents the layout tool for the selected report.
        Dim oListItem As cListItem
        oListItem = CType(lst.SelectedItem, cListItem)
        Dim eId As RpIdentifier = CType(oListItem.Id, RpIdentifier)
        Dim sKey As String = oListItem.Key
        ' The layout goes through the same RpLayout helper as the fixed reports, so it reuses the
        ' controller just built.
        go_RpController = New clsRpController(eId, sKey, 0, Nothing)
        RpLayout()
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnSetup.Click
        ' -- Presents the setup tool(s) for the selected report.
        Dim oListItem As cListItem
        oListItem = CType(lst.SelectedItem, cListItem)
        Dim eId As RpIdentifier = CType(oListItem.Id, RpIdentifier)
        Dim sKey As String = oListItem.Key
        go_RpController = New clsRpController(eId, sKey, 0, Nothing)
        ' Only the state UI report asks for a date range first, and its setup opens only if that
        ' dialog returns OK. Identifiers other than these three open no dialog.
        Select Case go_RpController.Identifier
            Case RpIdentifier.RpCON_StateUI
                Dim frmDates As New frmRpDates
                If frmDates.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim frmSetup As New frmRpTX_StateUI_Setup
                    frmSetup.ShowDialog()
                End If
            Case RpIdentifier.RpCON_StateWageList
                Dim frmSetup As New frmRpTX_StateWageList_Setup
                frmSetup.ShowDialog()
            Case RpIdentifier.RpCON_StateWH
                Dim frmSetup As New frmRpTX_StateWH_Setup
                frmSetup.ShowDialog()
        End Select
    End Sub

#End Region

#Region " Form Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
    ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
    Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so F1 and the Help button both
        ' show the same topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The help topic opens against the main form, so one help key serves this whole selection
        ' form.
        cGenB.ShowHelpTopic(CType(fMain, Form), "RpCON")
    End Sub

#End Region

End Class
